/* Stand-in for the Windows library advapi32.dll, built as libadvapi32.so off Windows.
 * Only GetUserNameA: the login name of the user running the process. */
#include <pwd.h>
#include <string.h>
#include <unistd.h>

int GetUserNameA(char *buffer, unsigned int *size)
{
    struct passwd *entry = getpwuid(geteuid());
    if (!entry)
        return 0;
    unsigned int needed = strlen(entry->pw_name) + 1;
    if (!buffer || *size < needed) {
        *size = needed;
        return 0;
    }
    memcpy(buffer, entry->pw_name, needed);
    *size = needed;
    return 1;
}
