/*
 * Replacement for the six kernel32.dll calls Cysaren.Shell.CpuUsage makes, which can't be had
 * here: CreateToolhelp32Snapshot, Process32First, Process32Next, OpenProcess, GetProcessTimes
 * and CloseHandle, served from /proc. Cysaren.dll.config maps kernel32.dll to this library.
 */
#include <ctype.h>
#include <dirent.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <unistd.h>

#define SNAPSHOT 1
#define PROCESS 2
#define INVALID_HANDLE_VALUE ((void *)-1)
#define TICKS_PER_SECOND 10000000ULL
#define UNIX_EPOCH_AS_FILETIME 11644473600ULL

typedef struct { uint32_t low, high; } FILETIME;

typedef struct {
    uint32_t dwSize;
    uint32_t cntUsage;
    uint32_t th32ProcessID;
    uintptr_t th32DefaultHeapID;
    uint32_t th32ModuleID;
    uint32_t cntThreads;
    uint32_t th32ParentProcessID;
    int32_t pcPriClassBase;
    uint32_t dwFlags;
    char szExeFile[260];
} PROCESSENTRY32;

typedef struct {
    int kind;
    uint32_t pid;      /* PROCESS */
    uint32_t *pids;    /* SNAPSHOT */
    size_t count, next;
} Handle;

/* Fields 3 and later of /proc/<pid>/stat; fields[0] is field 3. */
static int read_stat(uint32_t pid, unsigned long long fields[20])
{
    char path[64], line[1024];
    snprintf(path, sizeof path, "/proc/%u/stat", pid);
    FILE *f = fopen(path, "r");
    if (!f) return 0;
    char *ok = fgets(line, sizeof line, f);
    fclose(f);
    char *p = ok ? strrchr(line, ')') : NULL;
    if (!p) return 0;
    p += 2;
    for (int i = 0; i < 20; i++) {
        if (i == 0) { fields[0] = (unsigned char)*p; p += 1; continue; }
        fields[i] = strtoull(p, &p, 10);
    }
    return 1;
}

static void to_filetime(unsigned long long ticks, FILETIME *t)
{
    t->low = (uint32_t)ticks;
    t->high = (uint32_t)(ticks >> 32);
}

void *CreateToolhelp32Snapshot(uint32_t flags, uint32_t pid)
{
    (void)flags; (void)pid;
    DIR *dir = opendir("/proc");
    if (!dir) return INVALID_HANDLE_VALUE;
    Handle *h = calloc(1, sizeof *h);
    size_t capacity = 0;
    h->kind = SNAPSHOT;
    for (struct dirent *e; (e = readdir(dir)) != NULL;) {
        if (!isdigit((unsigned char)e->d_name[0])) continue;
        if (h->count == capacity) {
            capacity = capacity ? capacity * 2 : 256;
            h->pids = realloc(h->pids, capacity * sizeof *h->pids);
        }
        h->pids[h->count++] = (uint32_t)strtoul(e->d_name, NULL, 10);
    }
    closedir(dir);
    return h;
}

int Process32Next(void *handle, PROCESSENTRY32 *entry)
{
    Handle *h = handle;
    if (!h || h == INVALID_HANDLE_VALUE || h->kind != SNAPSHOT || entry->dwSize < sizeof *entry) return 0;
    while (h->next < h->count) {
        uint32_t pid = h->pids[h->next++];
        unsigned long long stat[20];
        char path[64];
        if (!read_stat(pid, stat)) continue; /* the process has ended */
        memset(&entry->cntUsage, 0, sizeof *entry - sizeof entry->dwSize);
        entry->th32ProcessID = pid;
        entry->th32ParentProcessID = (uint32_t)stat[1];
        entry->cntThreads = (uint32_t)stat[17];
        entry->pcPriClassBase = (int32_t)stat[15];
        snprintf(path, sizeof path, "/proc/%u/comm", pid);
        FILE *f = fopen(path, "r");
        if (f) {
            if (fgets(entry->szExeFile, sizeof entry->szExeFile, f))
                entry->szExeFile[strcspn(entry->szExeFile, "\n")] = 0;
            fclose(f);
        }
        return 1;
    }
    return 0;
}

int Process32First(void *handle, PROCESSENTRY32 *entry)
{
    Handle *h = handle;
    if (!h || h == INVALID_HANDLE_VALUE || h->kind != SNAPSHOT) return 0;
    h->next = 0;
    return Process32Next(handle, entry);
}

void *OpenProcess(uint32_t access, int inherit, uint32_t pid)
{
    (void)access; (void)inherit;
    unsigned long long stat[20];
    if (!read_stat(pid, stat)) return NULL;
    Handle *h = calloc(1, sizeof *h);
    h->kind = PROCESS;
    h->pid = pid;
    return h;
}

int GetProcessTimes(void *handle, FILETIME *creation, FILETIME *exit_time, FILETIME *kernel, FILETIME *user)
{
    Handle *h = handle;
    static unsigned long long boot; /* the boot time, read from /proc/stat once */
    unsigned long long stat[20];
    memset(creation, 0, sizeof *creation);
    memset(exit_time, 0, sizeof *exit_time);
    memset(kernel, 0, sizeof *kernel);
    memset(user, 0, sizeof *user);
    if (!h || h == INVALID_HANDLE_VALUE || h->kind != PROCESS || !read_stat(h->pid, stat)) return 0;
    unsigned long long hz = (unsigned long long)sysconf(_SC_CLK_TCK);
    if (boot == 0) {
        char line[256];
        FILE *f = fopen("/proc/stat", "r");
        while (f && fgets(line, sizeof line, f))
            if (sscanf(line, "btime %llu", &boot) == 1) break;
        if (f) fclose(f);
    }
    to_filetime(stat[11] * TICKS_PER_SECOND / hz, user);   /* utime, field 14 */
    to_filetime(stat[12] * TICKS_PER_SECOND / hz, kernel); /* stime, field 15 */
    to_filetime((boot + UNIX_EPOCH_AS_FILETIME) * TICKS_PER_SECOND + stat[19] * TICKS_PER_SECOND / hz, creation); /* starttime, field 22 */
    return 1;
}

int CloseHandle(void *handle)
{
    Handle *h = handle;
    if (!h || h == INVALID_HANDLE_VALUE) return 0;
    free(h->pids);
    free(h);
    return 1;
}
