/* Stand-in for the two kernel32.dll entry points X2 reaches on Linux (mapped by <dllmap> in
   X2.exe.config). Linux has no volume serials and no 8.3 names: GetVolumeInformation reports an
   unnamed volume with serial 0, and GetShortPathNameA hands the long path back unchanged. */
#include <stdint.h>
#include <string.h>

uint32_t GetVolumeInformation(const char *root, char *name, uint32_t name_size, uint32_t *serial,
                              uint32_t *max_component, uint32_t *flags, char *fs_name, uint32_t fs_size)
{
    if (name && name_size) name[0] = 0;
    if (fs_name && fs_size) fs_name[0] = 0;
    if (serial) *serial = 0;
    if (max_component) *max_component = 255;
    if (flags) *flags = 0;
    return 1;
}

uint32_t GetShortPathNameA(const char *long_path, char *short_path, uint32_t size)
{
    uint32_t len = (uint32_t)strlen(long_path);
    if (len >= size) return len + 1;
    memcpy(short_path, long_path, (size_t)len);
    return len;
}
