/* Stand-in for the Windows calls that frmMain declares: ExitWindowsEx (user32), GetCurrentProcess and
   CloseHandle (kernel32), OpenProcessToken, LookupPrivilegeValueA and AdjustTokenPrivileges (advapi32).
   Windows' session and power management is not rebuilt: this ends no session and restarts nothing.
   It keeps the process token's shutdown privilege as Windows does, and ExitWindowsEx records each
   request that it accepts, its flags as a number, one line each: appended to the file that the
   environment variable EXITWINDOWSEX_LOG names, else on standard output.
   Built as libkernel32.so, with libuser32.so and libadvapi32.so linked to it, so that Mono finds
   it for the Declares through LD_LIBRARY_PATH and the three names share one state. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define CURRENT_PROCESS (-1)
#define TOKEN_ADJUST_PRIVILEGES 0x20
#define SE_PRIVILEGE_ENABLED 2
#define SE_SHUTDOWN_PRIVILEGE 19
#define EWX_SHUTDOWN 1
#define EWX_REBOOT 2
#define EWX_POWEROFF 8

typedef struct { int LowPart; int HighPart; } LUID;
typedef struct { int PrivilegeCount; LUID Luid; int Attributes; } TOKEN_PRIVILEGES;

static int *token_access; /* the access each token handle was opened with; handle n is entry n - 1 */
static int token_count;
static int shutdown_enabled;

int GetCurrentProcess(void) { return CURRENT_PROCESS; }

int OpenProcessToken(int process, int desired_access, int *token)
{
    int *grown;
    if (!(grown = realloc(token_access, (token_count + 1) * sizeof *grown)))
        return 0;
    token_access = grown;
    token_access[token_count++] = desired_access;
    *token = token_count;
    return 1;
}

int CloseHandle(int handle)
{
    if (handle < 1 || handle > token_count)
        return 0;
    token_access[handle - 1] = 0; /* a closed token can adjust nothing */
    return 1;
}

int LookupPrivilegeValueA(const char *system_name, const char *name, LUID *luid)
{
    if (strcmp(name, "SeShutdownPrivilege") != 0)
        return 0;
    luid->LowPart = SE_SHUTDOWN_PRIVILEGE;
    luid->HighPart = 0;
    return 1;
}

int AdjustTokenPrivileges(int token, int disable_all, TOKEN_PRIVILEGES *new_state, int buffer_length,
                          TOKEN_PRIVILEGES *previous_state, int *return_length)
{
    if (token < 1 || token > token_count || !(token_access[token - 1] & TOKEN_ADJUST_PRIVILEGES))
        return 0;
    if (new_state->Luid.LowPart == SE_SHUTDOWN_PRIVILEGE && new_state->Luid.HighPart == 0)
        shutdown_enabled = (new_state->Attributes & SE_PRIVILEGE_ENABLED) != 0;
    return 1;
}

int ExitWindowsEx(int flags, int reserved)
{
    const char *path = getenv("EXITWINDOWSEX_LOG");
    FILE *log;
    if ((flags & (EWX_SHUTDOWN | EWX_REBOOT | EWX_POWEROFF)) && !shutdown_enabled)
        return 0;
    if (!(log = path ? fopen(path, "a") : stdout))
        return 0;
    fprintf(log, "%d\n", flags);
    return (log == stdout ? fflush(log) : fclose(log)) == 0;
}
