/* Stand-in for kernel32.dll, which is not to be had here: only Sleep, which FWU1768 calls. */
#include <stdint.h>
#include <time.h>

void Sleep(uint32_t dwMilliseconds)
{
    struct timespec t = { dwMilliseconds / 1000, (long)(dwMilliseconds % 1000) * 1000000L };
    nanosleep(&t, NULL);
}
