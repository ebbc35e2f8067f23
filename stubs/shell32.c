/* Stand-in for shell32.dll on this machine: only DragQueryFileW, the member SF calls.
   It reads a real HDROP: a DROPFILES header whose pFiles is the offset of the list, then the
   file names in UTF-16, each ended by a NUL, the list ended by one more NUL. */
#include <stdint.h>
#include <string.h>

typedef struct { uint32_t pFiles; int32_t x, y, fNC, fWide; } DROPFILES;

uint32_t DragQueryFileW(const DROPFILES *hDrop, uint32_t iFile, uint16_t *buffer, uint32_t cch)
{
    const uint16_t *name = (const uint16_t *)((const char *)hDrop + hDrop->pFiles);
    uint32_t count = 0, length;
    for (; *name; name += length + 1, count++) {
        for (length = 0; name[length]; length++)
            ;
        if (count != iFile)
            continue;
        if (!buffer)
            return length;
        if (!cch)
            return 0;
        if (length > cch - 1)
            length = cch - 1;
        memcpy(buffer, name, length * sizeof *name);
        buffer[length] = 0;
        return length;
    }
    return iFile == 0xFFFFFFFF ? count : 0;
}
