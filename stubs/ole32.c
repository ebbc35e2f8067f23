/* Stand-in for ole32.dll on this machine: only ReleaseStgMedium, the member SF calls.
   Under Mono a ByRef STGMEDIUM arrives in managed field order: pUnkForRelease, tymed, then the
   HGLOBAL, which Marshal.AllocHGlobal took from malloc. */
#include <stdlib.h>

typedef struct { void *pUnkForRelease; unsigned int tymed; void *hGlobal; } STGMEDIUM;

void ReleaseStgMedium(STGMEDIUM *medium)
{
    if (medium->tymed == 1 /* TYMED_HGLOBAL */)
        free(medium->hGlobal);
    medium->tymed = 0;
    medium->hGlobal = NULL;
}
