/* Stand-in for winmm.dll's timeGetTime: milliseconds from a monotonic clock. Mono finds it as
   libwinmm.so beside the exe for the program's Declare ... Lib "winmm.dll", which reads a Long. */
#include <time.h>

long long timeGetTime(void)
{
    struct timespec now;
    clock_gettime(CLOCK_MONOTONIC, &now);
    return (long long)now.tv_sec * 1000 + now.tv_nsec / 1000000;
}
