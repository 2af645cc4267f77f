/* Stand-in for kernel32.dll's GetTickCount, which the program calls through P/Invoke: built
 * into libkernel32.so beside autotyper.exe on non-Windows machines. It gives milliseconds
 * from a monotonic clock as a 32-bit DWORD, which wraps as Windows' count does. */
#include <time.h>

unsigned int GetTickCount(void)
{
    struct timespec now;
    clock_gettime(CLOCK_MONOTONIC, &now);
    return (unsigned int)((long long)now.tv_sec * 1000 + now.tv_nsec / 1000000);
}
