/* Stand-in for Windows' naming of processes after their program file.
 * On Windows, DapFtpServer.exe runs as process "DapFtpServer", and DapAdminServer finds, checks and
 * stops programs with Process.GetProcessesByName. Under Mono every program runs in a process named
 * after the runtime ("mono-sgen"): Mono names a process by /proc/<pid>/exe (and, for a process it
 * started itself, by the runtime it started it with).
 * Preloaded (LD_PRELOAD, set in DIR/env by stubs/install.d/30-procname.sh) into the programs' processes:
 * when a Mono runtime is started on a program X.exe, it forks, and the new process runs the same
 * command line with a hard link named X of the runtime in $PROCNAME_DIR, so it is named X and is not
 * the starter's own child. The first process waits for it as "procname-wait" and ends with it
 * (and if the waiter is killed, X is killed too). Arguments, working folder and environment stay the
 * same, so X.exe and its X.exe.config load as before. Any other process is left alone. */
#define _GNU_SOURCE
#include <errno.h>
#include <limits.h>
#include <signal.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/prctl.h>
#include <sys/wait.h>
#include <unistd.h>

static const char *base(const char *p)
{
    const char *b = p;
    for (; *p; p++)
        if (*p == '/' || *p == '\\') b = p + 1;
    return b;
}

/* a hard link named `name` in `dir` of the runtime the installer put there as mono-runtime */
static int runtime_named(const char *dir, const char *name, char *target)
{
    char runtime[PATH_MAX];
    snprintf(runtime, PATH_MAX, "%s/mono-runtime", dir);
    snprintf(target, PATH_MAX, "%s/%s", dir, name);
    return access(target, X_OK) == 0 || link(runtime, target) == 0 || access(target, X_OK) == 0;
}

__attribute__((constructor)) static void name_process(int argc, char **argv)
{
    const char *dir = getenv("PROCNAME_DIR"), *wait = getenv("PROCNAME_WAIT");
    char exe[PATH_MAX], target[PATH_MAX], waiter[PATH_MAX], name[NAME_MAX + 1];
    ssize_t n = readlink("/proc/self/exe", exe, sizeof exe - 1);
    if (!dir || !argv || n <= 0) return;
    exe[n] = 0;
    if (wait && strcmp(base(exe), "procname-wait") == 0) {          /* the waiter */
        int status;
        while (waitpid(atoi(wait), &status, 0) < 0)
            if (errno != EINTR) _exit(1);
        if (WIFSIGNALED(status)) { signal(WTERMSIG(status), SIG_DFL); raise(WTERMSIG(status)); }
        _exit(WEXITSTATUS(status));
    }
    size_t dirLen = strlen(dir);
    int inDir = strncmp(exe, dir, dirLen) == 0 && exe[dirLen] == '/' && !strchr(exe + dirLen + 1, '/');
    if (strncmp(base(exe), "mono", 4) != 0 && !inDir) return;         /* not a Mono runtime */
    for (int i = 1; i < argc; i++) {
        size_t len = strlen(argv[i]);
        if (len < 5 || strcasecmp(argv[i] + len - 4, ".exe") != 0) continue;
        const char *b = base(argv[i]);
        if (strlen(b) - 4 > NAME_MAX) return;
        memcpy(name, b, strlen(b) - 4);
        name[strlen(b) - 4] = 0;
        if (strcmp(base(exe), name) == 0) return;                   /* already named: run X */
        if (!runtime_named(dir, name, target) || !runtime_named(dir, "procname-wait", waiter)) return;
        pid_t starter = getpid(), child = fork();
        if (child < 0) return;
        if (child == 0) {
            prctl(PR_SET_PDEATHSIG, SIGKILL);
            if (getppid() != starter) _exit(1);
            argv[0] = target;
            execv(target, argv);
            _exit(127);
        }
        char pid[16];
        snprintf(pid, sizeof pid, "%d", (int)child);
        setenv("PROCNAME_WAIT", pid, 1);
        execl(waiter, "procname-wait", (char *)NULL);
        _exit(1);
    }
}
