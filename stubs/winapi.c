/* Stand-in for the two Windows API functions that CUser calls, kernel32's GetComputerNameA
 * and Advapi32's GetUserName, for running under Mono where no Windows DLL can be had.
 * Built as libkernel32.so and libAdvapi32.so; both read the real values from the system. */
#include <pwd.h>
#include <string.h>
#include <unistd.h>

/* Copies name into buffer when it fits in *size characters with its terminator. */
static int copy_name(const char *name, char *buffer, int *size)
{
    int len = (int)strlen(name);
    if (len >= *size) {
        *size = len + 1;
        return 0;
    }
    memcpy(buffer, name, len + 1);
    *size = len;
    return 1;
}

int GetComputerNameA(char *buffer, int *size)
{
    char name[256];
    if (gethostname(name, sizeof name) != 0)
        return 0;
    name[sizeof name - 1] = '\0';
    return copy_name(name, buffer, size);
}

int GetUserName(char *buffer, int *size)
{
    struct passwd *user = getpwuid(geteuid());
    return user != NULL && copy_name(user->pw_name, buffer, size);
}
