/*
 * Stand-in for the Win32 file-mapping calls of kernel32.dll that the add-in and the stand-in
 * peer import, over POSIX shared memory (shm_open and mmap). A named section "Local\X" is the
 * shared-memory object "/Local_X"; it outlives its handles, as the peers reopen it by name.
 * Mono maps the DllImports here through a dllmap (dll="i:kernel32.dll").
 */
#include <errno.h>
#include <fcntl.h>
#include <pthread.h>
#include <stdint.h>
#include <stdio.h>
#include <string.h>
#include <sys/mman.h>
#include <sys/stat.h>
#include <unistd.h>

#define MAX_HANDLES 64
#define MAX_VIEWS 256
#define ERROR_FILE_NOT_FOUND 2
#define ERROR_INVALID_HANDLE 6
#define ERROR_NOT_ENOUGH_MEMORY 8
#define ERROR_ALREADY_EXISTS 183

static pthread_mutex_t lock = PTHREAD_MUTEX_INITIALIZER;
static int handles[MAX_HANDLES];             /* fd + 1 of each open section, 0 when free */
static struct { void *addr; size_t length; } views[MAX_VIEWS];
static __thread uint32_t last_error;

static void shm_name(const char *name, char *out, size_t size)
{
    snprintf(out, size, "/%s", name);
    for (char *c = out + 1; *c; c++)
        if (*c == '\\' || *c == '/')
            *c = '_';
}

static intptr_t add_handle(int fd)
{
    pthread_mutex_lock(&lock);
    for (int i = 0; i < MAX_HANDLES; i++)
        if (handles[i] == 0) {
            handles[i] = fd + 1;
            pthread_mutex_unlock(&lock);
            return i + 1;
        }
    pthread_mutex_unlock(&lock);
    close(fd);
    last_error = ERROR_NOT_ENOUGH_MEMORY;
    return 0;
}

static int handle_fd(intptr_t handle)
{
    if (handle < 1 || handle > MAX_HANDLES || handles[handle - 1] == 0)
        return -1;
    return handles[handle - 1] - 1;
}

/* Opens the named section, creating it with the given maximum size when it does not exist. */
intptr_t CreateFileMapping(intptr_t file, void *attributes, uint32_t protect,
                           uint32_t size_high, uint32_t size_low, const char *name)
{
    char path[256];
    shm_name(name ? name : "anonymous", path, sizeof path);
    int fd = shm_open(path, O_RDWR | O_CREAT | O_EXCL, 0600);
    last_error = 0;
    if (fd < 0 && errno == EEXIST) {
        fd = shm_open(path, O_RDWR, 0600);
        last_error = ERROR_ALREADY_EXISTS;
    } else if (fd >= 0 && ftruncate(fd, ((off_t)size_high << 32) | size_low) != 0) {
        close(fd);
        shm_unlink(path);
        fd = -1;
    }
    if (fd < 0) {
        last_error = ERROR_NOT_ENOUGH_MEMORY;
        return 0;
    }
    return add_handle(fd);
}

/* Opens a section that exists already. */
intptr_t OpenFileMapping(uint32_t access, int inherit, const char *name)
{
    char path[256];
    shm_name(name, path, sizeof path);
    int fd = shm_open(path, O_RDWR, 0600);
    if (fd < 0) {
        last_error = ERROR_FILE_NOT_FOUND;
        return 0;
    }
    last_error = 0;
    return add_handle(fd);
}

/* Maps the given number of bytes from the offset; 0 bytes maps the whole section. */
void *MapViewOfFile(intptr_t handle, uint32_t access, uint32_t offset_high,
                    uint32_t offset_low, uint32_t bytes)
{
    int fd = handle_fd(handle);
    if (fd < 0) {
        last_error = ERROR_INVALID_HANDLE;
        return NULL;
    }
    off_t offset = ((off_t)offset_high << 32) | offset_low;
    size_t length = bytes;
    if (length == 0) {
        struct stat st;
        fstat(fd, &st);
        length = st.st_size - offset;
    }
    void *addr = mmap(NULL, length, PROT_READ | PROT_WRITE, MAP_SHARED, fd, offset);
    if (addr == MAP_FAILED) {
        last_error = ERROR_NOT_ENOUGH_MEMORY;
        return NULL;
    }
    pthread_mutex_lock(&lock);
    for (int i = 0; i < MAX_VIEWS; i++)
        if (views[i].addr == NULL) {
            views[i].addr = addr;
            views[i].length = length;
            pthread_mutex_unlock(&lock);
            last_error = 0;
            return addr;
        }
    pthread_mutex_unlock(&lock);
    munmap(addr, length);
    last_error = ERROR_NOT_ENOUGH_MEMORY;
    return NULL;
}

int UnmapViewOfFile(void *addr)
{
    pthread_mutex_lock(&lock);
    for (int i = 0; i < MAX_VIEWS; i++)
        if (addr != NULL && views[i].addr == addr) {
            munmap(addr, views[i].length);
            views[i].addr = NULL;
            pthread_mutex_unlock(&lock);
            return 1;
        }
    pthread_mutex_unlock(&lock);
    last_error = ERROR_INVALID_HANDLE;
    return 0;
}

int CloseHandle(intptr_t handle)
{
    int fd = handle_fd(handle);
    if (fd < 0) {
        last_error = ERROR_INVALID_HANDLE;
        return 0;
    }
    handles[handle - 1] = 0;
    close(fd);
    return 1;
}

uint32_t GetLastError(void)
{
    return last_error;
}
