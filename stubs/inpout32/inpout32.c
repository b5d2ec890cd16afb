/*
 * Stand-in for inpout32.dll, the Windows port I/O driver, and for the device behind it: the
 * PC's Super I/O chip (index port 0x4E, data port 0x4F) and the card reader's AVR on its GPIO
 * register 0xE5 (bit 0 Reset, bit 1 SCK, bit 2 MISO, bit 3 MOSI).
 *
 * The device's memory is one file, mapped shared, so that every program sees one reader.
 * Path: $INPOUT32_STATE (default /tmp/inpout32.state). A new file gets blank flash, fuses
 * 62/DF/F9 and the EEPROM from the Intel HEX image $INPOUT32_EEPROM (default: the build's
 * stubs/inpout32/eeprom.hex). Layout of the file:
 *   0x00000  flash, 128 KB, word w at byte 2w (low) and 2w+1 (high)
 *   0x20000  EEPROM, 1 KB
 *   0x20400  fuses: low, high, extended
 *   0x20404  wake pulses counted while the AVR runs, 32-bit little-endian
 * e.g. od -A d -t u1 -j $((0x20000+143)) -N 2 FILE gives the brightness and the dim timeout.
 */
#include <fcntl.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/mman.h>
#include <unistd.h>

#ifndef EEPROM_IMAGE
#define EEPROM_IMAGE "eeprom.hex"
#endif

struct device {
    unsigned char flash[0x20000];
    unsigned char eeprom[0x400];
    unsigned char fuse[3];
    unsigned char pad;
    unsigned int wakes;
};

static struct device *dev;
static unsigned char reg[256], selected;
static unsigned char in[4], reply[4], miso, ext_address;
static int bits;
static unsigned char page[64], eepage[4];

static void load_image(const char *path)
{
    char line[600];
    unsigned count, address, type, value, i;
    FILE *f = fopen(path, "r");
    if (!f)
        return;
    while (fgets(line, sizeof line, f)) {
        if (sscanf(line, ":%2x%4x%2x", &count, &address, &type) != 3 || type != 0)
            continue;
        for (i = 0; i < count && sscanf(line + 9 + 2 * i, "%2x", &value) == 1; i++)
            dev->eeprom[(address + i) & 0x3FF] = value;
    }
    fclose(f);
}

static void open_device(void)
{
    const char *path = getenv("INPOUT32_STATE"), *image = getenv("INPOUT32_EEPROM");
    int fd, fresh;
    memset(reg, 0xFF, sizeof reg);
    memset(page, 0xFF, sizeof page);
    memset(eepage, 0xFF, sizeof eepage);
    fd = open(path ? path : "/tmp/inpout32.state", O_RDWR | O_CREAT, 0666);
    fresh = lseek(fd, 0, SEEK_END) < (off_t)sizeof *dev;
    if (fresh && ftruncate(fd, sizeof *dev) != 0) {
        perror("inpout32 state");
        exit(1);
    }
    dev = mmap(NULL, sizeof *dev, PROT_READ | PROT_WRITE, MAP_SHARED, fd, 0);
    close(fd);
    if (fresh) {
        memset(dev, 0xFF, sizeof *dev);
        memcpy(dev->fuse, "\x62\xDF\xF9", 3);
        dev->wakes = 0;
        load_image(image ? image : EEPROM_IMAGE);
    }
}

/* Runs a whole 32-bit instruction; reads answer before its fourth byte, in reply[3]. */
static void execute(int complete)
{
    unsigned word = (in[1] << 8 | in[2]) & 0xFFFF, ee = (in[1] << 8 | in[2]) & 0x3FF;
    if (!complete) {
        switch (in[0]) {
        case 0x20: reply[3] = dev->flash[2 * word]; break;
        case 0x28: reply[3] = dev->flash[2 * word + 1]; break;
        case 0xA0: reply[3] = dev->eeprom[ee]; break;
        case 0x50: reply[3] = dev->fuse[in[1] == 0x08 ? 2 : 0]; break;
        case 0x58: reply[3] = dev->fuse[1]; break;
        default: reply[3] = 0; /* F0 poll: always ready */
        }
        return;
    }
    switch (in[0]) {
    case 0xAC:
        if (in[1] == 0x80) memset(dev->flash, 0xFF, sizeof dev->flash);
        if (in[1] == 0xA0) dev->fuse[0] = in[3];
        if (in[1] == 0xA8) dev->fuse[1] = in[3];
        if (in[1] == 0xA4) dev->fuse[2] = in[3];
        break;
    case 0x40: page[2 * (in[2] & 31)] = in[3]; break;
    case 0x48: page[2 * (in[2] & 31) + 1] = in[3]; break;
    case 0x4C:
        memcpy(dev->flash + 2 * (word & ~31u), page, sizeof page);
        memset(page, 0xFF, sizeof page);
        break;
    case 0x4D: ext_address = in[2]; break;
    case 0xC0: dev->eeprom[ee] = in[3]; break;
    case 0xC1: eepage[in[2] & 3] = in[3]; break;
    case 0xC2:
        memcpy(dev->eeprom + (ee & ~3u), eepage, sizeof eepage);
        memset(eepage, 0xFF, sizeof eepage);
        break;
    }
}

/* A rising SCK edge: a wake pulse while Reset is high, else one bit of the instruction. */
static void clock_edge(unsigned char value)
{
    int byte = bits / 8;
    if (value & 1) {
        dev->wakes++;
        return;
    }
    in[byte] = in[byte] << 1 | (value >> 3 & 1);
    if (bits % 8 == 0) {
        reply[byte] = byte ? in[byte - 1] : 0;
        if (byte == 3)
            execute(0);
    }
    miso = reply[byte] >> (7 - bits % 8) & 1;
    if (++bits == 32) {
        execute(1);
        bits = 0;
    }
}

static void write_gpio(unsigned char value)
{
    unsigned char old = reg[0xE5];
    reg[0xE5] = value;
    if ((old & 1) && !(value & 1))
        bits = 0;
    if (!(old & 2) && (value & 2))
        clock_edge(value);
}

int Inp32(int port)
{
    if (!dev)
        open_device();
    if (port != 0x4F)
        return selected;
    if (selected == 0xE5)
        return (reg[0xE5] & ~4) | ((reg[0xE5] & 1) ? 0 : miso << 2);
    return reg[selected];
}

void Out32(int port, int value)
{
    if (!dev)
        open_device();
    if (port == 0x4E)
        selected = value;
    else if (selected == 0xE5)
        write_gpio(value);
    else if (port == 0x4F)
        reg[selected] = value;
}
