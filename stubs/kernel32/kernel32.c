/*
 * Stand-in for kernel32's GetLongPathNameA, which part 002's Module General declares and
 * GetLongFilename calls. Windows DLLs can't be had here; Mono loads this shared library
 * (libkernel32.so) for the Declare instead. On Linux a path has no short form, so the long
 * name of an existing path is the path itself.
 */
#include <string.h>
#include <unistd.h>

unsigned int GetLongPathNameA(const char *shortPath, char *longPath, unsigned int bufferLength)
{
    size_t length;

    if (shortPath == NULL || access(shortPath, F_OK) != 0)
        return 0;
    length = strlen(shortPath);
    /* Too small a buffer: the size needed, terminating null included. */
    if (longPath == NULL || length + 1 > bufferLength)
        return (unsigned int)(length + 1);
    memcpy(longPath, shortPath, length + 1);
    return (unsigned int)length;
}
