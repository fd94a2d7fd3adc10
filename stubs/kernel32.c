/* Stand-in for Windows's kernel32 volume I/O, for running SSD Tool under Mono, where there is no
   kernel32 and no disk device to ask. It exports only the three functions that Alignment.vb
   declares and answers from a disk table: the text file named by KERNEL32_DISKS, a line a volume,
   "name offset cache", e.g. "/ 1048576 1" for "\\.\/" starting at 1048576 bytes with its write
   cache enabled. Build: gcc -shared -fPIC -o stubs/libkernel32.so stubs/kernel32.c */
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

#define INVALID_HANDLE_VALUE ((void *)(intptr_t)-1)
#define IOCTL_DISK_GET_PARTITION_INFO_EX 0x70048
#define IOCTL_DISK_GET_CACHE_INFORMATION 0x740D4

struct volume { long long offset; int cache; };

void *CreateFile(const char *name, uint32_t access, uint32_t share, void *security,
                 uint32_t disposition, uint32_t flags, void *template_file)
{
    const char *table = getenv("KERNEL32_DISKS");
    char line_name[256];
    struct volume found;
    FILE *f;

    if (strncmp(name, "\\\\.\\", 4) != 0 || !table || !(f = fopen(table, "r")))
        return INVALID_HANDLE_VALUE;
    name += 4;
    while (fscanf(f, "%255s %lld %d", line_name, &found.offset, &found.cache) == 3) {
        if (strcmp(line_name, name) == 0) {
            struct volume *v = malloc(sizeof *v);
            *v = found;
            fclose(f);
            return v;
        }
    }
    fclose(f);
    return INVALID_HANDLE_VALUE;
}

int DeviceIoControl(void *device, uint32_t code, void *in, uint32_t in_size, unsigned char *out,
                    uint32_t out_size, uint32_t *returned, void *overlapped)
{
    struct volume *v = device;

    if (code == IOCTL_DISK_GET_PARTITION_INFO_EX && out_size >= 144) {
        memset(out, 0, 144);
        memcpy(out + 8, &v->offset, 8); /* PARTITION_INFORMATION_EX.StartingOffset */
        *returned = 144;
        return 1;
    }
    if (code == IOCTL_DISK_GET_CACHE_INFORMATION && out_size >= 24) {
        memset(out, 0, 24);
        out[2] = (unsigned char)v->cache; /* DISK_CACHE_INFORMATION.WriteCacheEnabled */
        *returned = 24;
        return 1;
    }
    return 0;
}

int CloseHandle(void *object)
{
    free(object);
    return 1;
}
