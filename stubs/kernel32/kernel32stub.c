/* Stand-in for the Windows kernel32 functions that brineTro's Declares call on Linux:
 * GetPrivateProfileStringA / WritePrivateProfileStringA (sectioned INI files, modReadConfigFile,
 * modMergeAndSplit) and CreateProcessA / WaitForSingleObject / CloseHandle (ShellProcess.ExecuteBatch).
 * Mono maps "kernel32" to this library with <dllmap dll="kernel32" target="libkernel32stub.so"/>.
 * Build: gcc -shared -fPIC -O2 -o libkernel32stub.so kernel32stub.c -lpthread */
#define _GNU_SOURCE
#include <ctype.h>
#include <errno.h>
#include <pthread.h>
#include <signal.h>
#include <spawn.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <strings.h>
#include <sys/wait.h>
#include <time.h>

extern char **environ;

/* ---------- INI files ---------- */

static char *unixpath(const char *p)
{
    char *s = strdup(p), *c;
    for (c = s; *c; c++)
        if (*c == '\\') *c = '/';
    return s;
}

static char *trim(char *s)
{
    char *e;
    while (isspace((unsigned char)*s)) s++;
    e = s + strlen(s);
    while (e > s && isspace((unsigned char)e[-1])) *--e = 0;
    return s;
}

/* Reads the file into lines without their terminators; *crlf tells if it used \r\n. */
static char **read_lines(const char *file, int *count, int *crlf)
{
    char *path = unixpath(file), *buf = NULL, **lines = NULL;
    size_t cap = 0;
    ssize_t n;
    FILE *f = fopen(path, "r");
    free(path);
    *count = 0;
    *crlf = 0;
    if (!f) return NULL;
    while ((n = getline(&buf, &cap, f)) >= 0) {
        if (n > 0 && buf[n - 1] == '\n') buf[--n] = 0;
        if (n > 0 && buf[n - 1] == '\r') { buf[--n] = 0; *crlf = 1; }
        lines = realloc(lines, sizeof(char *) * (*count + 1));
        lines[(*count)++] = strdup(buf);
    }
    free(buf);
    fclose(f);
    return lines;
}

static void free_lines(char **lines, int count)
{
    for (int i = 0; i < count; i++) free(lines[i]);
    free(lines);
}

/* -1: not a "[section]" line; 1: the section named name (case-insensitive); 0: another one. */
static int is_section(const char *line, const char *name)
{
    char tmp[1024], *s, *e;
    snprintf(tmp, sizeof tmp, "%s", line);
    s = trim(tmp);
    if (*s != '[' || !(e = strchr(s, ']'))) return -1;
    *e = 0;
    return strcasecmp(trim(s + 1), name) == 0;
}

/* Key of a "key=value" line equal to name? Sets *value to the trimmed text after '='. */
static int is_key(char *scratch, const char *line, const char *name, char **value)
{
    char *eq;
    strcpy(scratch, line);
    if (!(eq = strchr(scratch, '='))) return 0;
    *eq = 0;
    if (strcasecmp(trim(scratch), name) != 0) return 0;
    *value = trim(eq + 1);
    return 1;
}

int GetPrivateProfileStringA(const char *app, const char *key, const char *def, char *ret, int size, const char *file)
{
    int count, crlf, insec = 0, found = 0;
    char **lines = read_lines(file, &count, &crlf), *value = NULL, *scratch = NULL, *dcopy;
    size_t len;
    if (size <= 0) { free_lines(lines, count); return 0; }
    for (int i = 0; i < count && !found && app && key; i++) {
        int sec = is_section(lines[i], app);
        if (sec >= 0) { insec = sec; continue; }
        if (!insec) continue;
        free(scratch);
        scratch = malloc(strlen(lines[i]) + 1);
        if (is_key(scratch, lines[i], key, &value)) found = 1;
    }
    dcopy = strdup(def ? def : "");
    if (!found) value = trim(dcopy);
    len = strlen(value);
    /* surrounding quotes are stripped, as the Windows function does */
    if (found && len >= 2 && (value[0] == '"' || value[0] == '\'') && value[len - 1] == value[0]) {
        value++;
        len -= 2;
    }
    if (len > (size_t)size - 1) len = size - 1;
    memcpy(ret, value, len);
    ret[len] = 0;
    free(scratch);
    free(dcopy);
    free_lines(lines, count);
    return (int)len;
}

int WritePrivateProfileStringA(const char *app, const char *key, const char *value, const char *file)
{
    int count, crlf, sec_start = -1, last = -1, keyline = -1, ok;
    char **lines = read_lines(file, &count, &crlf), *path, *scratch, *v;
    FILE *f;
    if (!app || !key) { free_lines(lines, count); return 0; }
    for (int i = 0; i < count && keyline < 0; i++) {
        int sec = is_section(lines[i], app);
        if (sec >= 0) {                       /* a section header */
            if (sec_start >= 0) break;        /* the end of the section */
            if (sec == 1) sec_start = last = i;
            continue;
        }
        if (sec_start < 0) continue;
        scratch = strdup(lines[i]);
        if (*trim(scratch)) last = i;         /* new keys go after the last non-blank line */
        if (is_key(scratch, lines[i], key, &v)) keyline = i;
        free(scratch);
    }
    path = unixpath(file);
    f = fopen(path, "w");
    free(path);
    if (!f) { free_lines(lines, count); return 0; }
    const char *nl = crlf ? "\r\n" : "\n";
    for (int i = 0; i < count; i++) {
        if (i == keyline) {
            if (value) fprintf(f, "%s=%s%s", key, value, nl);   /* a null value deletes the key */
            continue;
        }
        fprintf(f, "%s%s", lines[i], nl);
        if (i == last && keyline < 0 && value) fprintf(f, "%s=%s%s", key, value, nl);
    }
    if (sec_start < 0 && value) fprintf(f, "[%s]%s%s=%s%s", app, nl, key, value, nl);
    ok = fclose(f) == 0;
    free_lines(lines, count);
    return ok;
}

/* ---------- processes ---------- */

/* Splits a Windows command line the way the C runtime does (quotes group, backslashes before a
 * quote escape it). Returns a NULL-terminated argv of newly allocated strings. */
static char **split_cmdline(const char *s, int *argc)
{
    char **argv = NULL, *arg;
    size_t n = strlen(s);
    *argc = 0;
    while (1) {
        int quoted = 0;
        size_t k = 0;
        while (*s == ' ' || *s == '\t') s++;
        if (!*s) break;
        arg = malloc(n + 1);
        while (*s && (quoted || (*s != ' ' && *s != '\t'))) {
            size_t bs = 0;
            while (*s == '\\') { bs++; s++; }
            if (*s == '"') {
                for (size_t j = 0; j < bs / 2; j++) arg[k++] = '\\';
                if (bs % 2) arg[k++] = '"';
                else quoted = !quoted;
                s++;
            } else {
                for (size_t j = 0; j < bs; j++) arg[k++] = '\\';
                if (*s && (quoted || (*s != ' ' && *s != '\t'))) arg[k++] = *s++;
            }
        }
        arg[k] = 0;
        argv = realloc(argv, sizeof(char *) * (*argc + 2));
        argv[(*argc)++] = arg;
    }
    if (!argv) argv = malloc(sizeof(char *));
    argv[*argc] = NULL;
    return argv;
}

/* A file that starts with "MZ" and ends in .exe is taken for a managed program to run with mono. */
static int is_exe(const char *path)
{
    size_t l = strlen(path);
    char mz[2] = {0, 0};
    FILE *f;
    if (l < 4 || strcasecmp(path + l - 4, ".exe") != 0 || !(f = fopen(path, "rb"))) return 0;
    if (fread(mz, 1, 2, f) != 2) mz[0] = 0;
    fclose(f);
    return mz[0] == 'M' && mz[1] == 'Z';
}

/* The child starts with no blocked signals and default handlers, whatever the runtime's thread had. */
static int spawn(pid_t *pid, const char *prog, char **argv)
{
    posix_spawnattr_t attr;
    sigset_t none, all;
    int rc;
    sigemptyset(&none);
    sigfillset(&all);
    posix_spawnattr_init(&attr);
    posix_spawnattr_setsigmask(&attr, &none);
    posix_spawnattr_setsigdefault(&attr, &all);
    posix_spawnattr_setflags(&attr, POSIX_SPAWN_SETSIGMASK | POSIX_SPAWN_SETSIGDEF);
    rc = posix_spawnp(pid, prog, NULL, &attr, argv, environ);
    posix_spawnattr_destroy(&attr);
    return rc;
}

typedef struct { int hProcess, hThread, dwProcessId, dwThreadId; } PROCESS_INFORMATION;

int CreateProcessA(int appName, char *cmdLine, int procAttr, int threadAttr, int inherit, int flags,
                   int env, int curDir, void *startupInfo, PROCESS_INFORMATION *pi)
{
    int argc, rc;
    pid_t pid;
    char **argv = split_cmdline(cmdLine ? cmdLine : "", &argc), *prog;
    (void)appName; (void)procAttr; (void)threadAttr; (void)inherit; (void)flags; (void)env; (void)curDir; (void)startupInfo;
    if (argc == 0) { free(argv); return 0; }
    prog = unixpath(argv[0]);
    if (is_exe(prog)) {
        char **margv = malloc(sizeof(char *) * (argc + 2));
        margv[0] = "mono";
        margv[1] = prog;
        for (int i = 1; i <= argc; i++) margv[i + 1] = argv[i];
        rc = spawn(&pid, "mono", margv);
        free(margv);
    } else {
        char *sargv[] = {"/bin/sh", "-c", cmdLine, NULL};
        rc = spawn(&pid, "/bin/sh", sargv);
    }
    free(prog);
    for (int i = 0; i < argc; i++) free(argv[i]);
    free(argv);
    if (rc != 0) return 0;
    /* the process id serves as the process handle */
    pi->hProcess = pid;
    pi->hThread = 0;
    pi->dwProcessId = pid;
    pi->dwThreadId = 0;
    return 1;
}

#define WAIT_OBJECT_0 0
#define WAIT_TIMEOUT 0x102
#define WAIT_FAILED (-1)

/* 1 when the child has ended (reaped now or before), 0 while it runs. */
static int ended(pid_t pid, int block)
{
    int status;
    pid_t r;
    do r = waitpid(pid, &status, block ? 0 : WNOHANG);
    while (r < 0 && errno == EINTR);
    return r != 0;
}

int WaitForSingleObject(int handle, int ms)
{
    struct timespec step = {0, 10 * 1000000};
    long waited = 0;
    if (handle <= 0) return WAIT_FAILED;
    if (ms == -1) { ended(handle, 1); return WAIT_OBJECT_0; }   /* INFINITE */
    while (!ended(handle, 0)) {
        if (waited >= ms) return WAIT_TIMEOUT;
        nanosleep(&step, NULL);
        waited += 10;
    }
    return WAIT_OBJECT_0;
}

static void *reap(void *arg)
{
    ended((pid_t)(long)arg, 1);
    return NULL;
}

/* Releasing the handle leaves the process running, as on Windows; a thread collects its exit. */
int CloseHandle(int handle)
{
    pthread_t t;
    if (handle <= 0) return 0;
    if (!ended(handle, 0) && pthread_create(&t, NULL, reap, (void *)(long)handle) == 0) pthread_detach(t);
    return 1;
}
