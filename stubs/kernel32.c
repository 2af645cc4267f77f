/* Stand-in for kernel32.dll's GetTickCount, which the program calls through P/Invoke: built
 * into libkernel32.so beside autotyper.exe on non-Windows machines. It gives milliseconds
 * from a monotonic clock, as the 64-bit Long that the program's declaration reads. */
#include <time.h>

long long GetTickCount(void)
{
    struct timespec now;
    clock_gettime(CLOCK_MONOTONIC, &now);
    return (long long)now.tv_sec * 1000 + now.tv_nsec / 1000000;
}
