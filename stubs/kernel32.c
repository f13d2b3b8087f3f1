/* Stand-in for the three Windows kernel32 calls the program declares: QueryPerformanceCounter
 * and QueryPerformanceFrequency (MOD_Timer) and Sleep (MOD_Communication). Built as kernel32.so
 * beside TZA500.exe; the dllmap in App.config points "kernel32.dll" and "Kernel32" at it. */
#include <time.h>

/* A counter of nanoseconds from the monotonic clock, so the frequency is 10^9 per second. */
short QueryPerformanceCounter(long long *count)
{
    struct timespec now;
    clock_gettime(CLOCK_MONOTONIC, &now);
    *count = (long long)now.tv_sec * 1000000000LL + now.tv_nsec;
    return 1;
}

short QueryPerformanceFrequency(long long *frequency)
{
    *frequency = 1000000000LL;
    return 1;
}

int Sleep(int milliseconds)
{
    struct timespec wait = { milliseconds / 1000, (long)(milliseconds % 1000) * 1000000L };
    nanosleep(&wait, 0);
    return 0;
}
