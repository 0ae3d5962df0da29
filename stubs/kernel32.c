/* Stand-in for kernel32's process-memory calls that mdlMain declares (OpenProcess,
   ReadProcessMemory, WriteProcessMemory, CloseHandle), built as libkernel32.so for Mono.
   The handle is the process id; reads and writes go to the other process with
   process_vm_readv and process_vm_writev, and fail when that process is gone. */
#define _GNU_SOURCE
#include <signal.h>
#include <stdint.h>
#include <sys/uio.h>

intptr_t OpenProcess(int access, int inherit, int pid)
{
    return pid > 0 && kill(pid, 0) == 0 ? pid : 0;
}

static int copy(intptr_t process, void *address, void *buffer, intptr_t size, intptr_t *done, int write)
{
    struct iovec local = { buffer, size }, remote = { address, size };
    ssize_t n = write ? process_vm_writev(process, &local, 1, &remote, 1, 0)
                      : process_vm_readv(process, &local, 1, &remote, 1, 0);

    if (done)
        *done = n < 0 ? 0 : n;
    return n == size;
}

int ReadProcessMemory(intptr_t process, void *address, void *buffer, intptr_t size, intptr_t *done)
{
    return copy(process, address, buffer, size, done, 0);
}

int WriteProcessMemory(intptr_t process, void *address, void *buffer, intptr_t size, intptr_t *done)
{
    return copy(process, address, buffer, size, done, 1);
}

int CloseHandle(intptr_t handle)
{
    return handle != 0;
}
