/* Stand-in for the one kernel32 function Module1 declares (GlobalAddAtomA), for Mono on Linux.
   Not the Windows DLL: a small in-process atom table. */
#include <stdlib.h>
#include <string.h>

static char *atoms[0x4000];
static int count;

/* The same name gives the same atom; a new name a new one (atoms start at 0xC000). */
short GlobalAddAtomA(const char *name)
{
    int i;
    if (name == NULL) return 0;
    for (i = 0; i < count; i++)
        if (strcmp(atoms[i], name) == 0) return (short)(0xC000 + i);
    if (count == 0x4000) return 0;
    atoms[count] = strdup(name);
    return (short)(0xC000 + count++);
}
