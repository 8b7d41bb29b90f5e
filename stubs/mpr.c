/* Stand-in for the Windows networking library mpr.dll, built as libmpr.so off Windows.
 * Only the calls VELRENIA makes: WNetAddConnection2A, WNetCancelConnection2A,
 * WNetGetConnectionA and WNetGetUserA. No share is mounted and the college's sign-in
 * service is not rebuilt (any password is taken): a connection is remembered, as Windows
 * remembers one made with CONNECT_UPDATE_PROFILE, as a line "local<TAB>remote<TAB>user" in
 * the file named by MPR_DRIVES, else ~/.mpr_drives, so it is still there at the next start. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>

#define NO_ERROR 0
#define ERROR_ALREADY_ASSIGNED 85
#define ERROR_MORE_DATA 234
#define ERROR_NOT_CONNECTED 2250

typedef struct {
    int dwScope, dwType, dwDisplayType, dwUsage;
    char *lpLocalName, *lpRemoteName, *lpComment, *lpProvider;
} NETRESOURCEA;

typedef struct { char local[64], remote[1024], user[512]; } connection;

static void drives_file(char *path, size_t size)
{
    const char *name = getenv("MPR_DRIVES");
    if (name && *name)
        snprintf(path, size, "%s", name);
    else
        snprintf(path, size, "%s/.mpr_drives", getenv("HOME") ? getenv("HOME") : ".");
}

/* Reads the remembered connections; returns how many, at most max. */
static int load(connection *list, int max)
{
    char path[4096], line[2048];
    int count = 0;
    drives_file(path, sizeof path);
    FILE *f = fopen(path, "r");
    if (!f)
        return 0;
    while (count < max && fgets(line, sizeof line, f)) {
        line[strcspn(line, "\r\n")] = 0;
        char *remote = strchr(line, '\t'), *user;
        if (!remote)
            continue;
        *remote++ = 0;
        user = strchr(remote, '\t');
        if (user)
            *user++ = 0;
        snprintf(list[count].local, sizeof list[count].local, "%s", line);
        snprintf(list[count].remote, sizeof list[count].remote, "%s", remote);
        snprintf(list[count].user, sizeof list[count].user, "%s", user ? user : "");
        count++;
    }
    fclose(f);
    return count;
}

static int save(const connection *list, int count)
{
    char path[4096];
    drives_file(path, sizeof path);
    FILE *f = fopen(path, "w");
    if (!f)
        return -1;
    for (int i = 0; i < count; i++)
        fprintf(f, "%s\t%s\t%s\n", list[i].local, list[i].remote, list[i].user);
    return fclose(f);
}

static int find(const connection *list, int count, const char *local)
{
    for (int i = 0; i < count; i++)
        if (local && strcasecmp(list[i].local, local) == 0)
            return i;
    return -1;
}

/* Copies text into a caller's buffer of *length chars, as the WNetGet calls do. */
static int give(const char *text, char *buffer, unsigned int *length)
{
    unsigned int needed = strlen(text) + 1;
    if (!buffer || *length < needed) {
        *length = needed;
        return ERROR_MORE_DATA;
    }
    memcpy(buffer, text, needed);
    return NO_ERROR;
}

int WNetAddConnection2A(NETRESOURCEA *resource, const char *password, const char *user, unsigned int flags)
{
    connection list[26];
    int count = load(list, 26);
    (void)password;
    (void)flags;
    if (find(list, count, resource->lpLocalName) >= 0)
        return ERROR_ALREADY_ASSIGNED;
    if (count == 26)
        return ERROR_ALREADY_ASSIGNED;
    snprintf(list[count].local, sizeof list[count].local, "%s", resource->lpLocalName);
    snprintf(list[count].remote, sizeof list[count].remote, "%s", resource->lpRemoteName ? resource->lpRemoteName : "");
    snprintf(list[count].user, sizeof list[count].user, "%s", user ? user : "");
    save(list, count + 1);
    return NO_ERROR;
}

int WNetCancelConnection2A(const char *name, unsigned int flags, int force)
{
    connection list[26];
    int count = load(list, 26), i = find(list, count, name);
    (void)flags;
    (void)force;
    if (i < 0)
        return ERROR_NOT_CONNECTED;
    list[i] = list[count - 1];
    save(list, count - 1);
    return NO_ERROR;
}

int WNetGetConnectionA(const char *local, char *remote, unsigned int *length)
{
    connection list[26];
    int count = load(list, 26), i = find(list, count, local);
    return i < 0 ? ERROR_NOT_CONNECTED : give(list[i].remote, remote, length);
}

int WNetGetUserA(const char *name, char *user, unsigned int *length)
{
    connection list[26];
    int count = load(list, 26), i = find(list, count, name);
    return i < 0 ? ERROR_NOT_CONNECTED : give(list[i].user, user, length);
}
