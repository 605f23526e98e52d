/*
 * Stand-in for the terminal's j2util.dll and the devices behind it, built as libj2util.so, which
 * Mono loads for "j2util.dll". It is not the maker's library: it plays the embedded controller
 * (ports 0x66 command and status, 0x62 data) and, behind the controller's registers, the card
 * reader's microcontroller with its serial programming interface, its flash, its EEPROM and the
 * one deed of its firmware that the utility relies on. Every answer is computed from what the
 * program wrote. After a write the microcontroller is busy for the write's time: it answers the
 * busy poll with 1 and ignores every other command until the time is up.
 *   J2UTIL_NO_MSR set: no reader answers (every byte clocked back is 0xFF).
 *   J2UTIL_IMAGE=file: flash and EEPROM are read from the file at load and written back to it
 *   after each write; unset, they live in memory only.
 */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <time.h>

#define FLASH_SIZE 0x40000
#define EEPROM_SIZE 0x400
#define PAGE_BYTES 64

#define REG_DIR 0x2A
#define REG_DOUT 0x2B
#define REG_MSR_READ 0x3A
#define REG_MSR_WRITE 0x3B
#define RESET 0x08

static unsigned char flash[FLASH_SIZE], eeprom[EEPROM_SIZE], page[PAGE_BYTES], eepage[4];
static unsigned char regs[256];

/* Controller: 0 idle, 1 index of a write next, 2 its data next, 3 index of a read next. */
static int ec_state;
static unsigned char ec_index, ec_out, ec_full;

/* Microcontroller: the command's bytes so far, programming enabled, extended address. */
static unsigned char cmd[4];
static int nbytes, enabled, ext, running = 1;
static double busy_until;

static double now(void)
{
    struct timespec t;
    clock_gettime(CLOCK_MONOTONIC, &t);
    return t.tv_sec + t.tv_nsec / 1e9;
}

static void save(void)
{
    const char *path = getenv("J2UTIL_IMAGE");
    FILE *f;
    if (!path || !(f = fopen(path, "wb")))
        return;
    fwrite(flash, 1, FLASH_SIZE, f);
    fwrite(eeprom, 1, EEPROM_SIZE, f);
    fclose(f);
}

__attribute__((constructor)) static void load(void)
{
    const char *path = getenv("J2UTIL_IMAGE");
    FILE *f;
    memset(flash, 0xFF, FLASH_SIZE);
    memset(eeprom, 0xFF, EEPROM_SIZE);
    memset(page, 0xFF, PAGE_BYTES);
    memset(eepage, 0xFF, 4);
    if (path && (f = fopen(path, "rb"))) {
        if (fread(flash, 1, FLASH_SIZE, f) == FLASH_SIZE)
            fread(eeprom, 1, EEPROM_SIZE, f);
        fclose(f);
    }
}

/* The reader's firmware at start: address 0 at 0xFF asks for the default settings, written in
 * the layout and encoding of the utility's SaveToMSR (the defaults of its Normal emulation). */
static void firmware_start(void)
{
    static const unsigned char basic[9] = {1, 1, 1, 1, 1, 1, 1, 1, 3};
    static const char *fields[13] = {"", "", "", "", "", "", "", "", "", "\r", "||||||", "`", "||||||`"};
    int i;
    if (eeprom[0] != 0xFF)
        return;
    memset(eeprom + 1, 0xFF, 139);
    memcpy(eeprom + 1, basic, 9);
    for (i = 0; i < 13; i++)
        memcpy(eeprom + 10 + i * 10, fields[i], strlen(fields[i]));
    eeprom[0] = 0;
    save();
}

/* Reset is low only while its pin is an output driven low; a pulse restarts the byte count. */
static void reset_line(void)
{
    int high = !(regs[REG_DIR] & RESET) || (regs[REG_DOUT] & RESET);
    if (high == running)
        return;
    running = high;
    nbytes = enabled = 0;
    if (high && !getenv("J2UTIL_NO_MSR"))
        firmware_start();
}

/* Carries out a whole 4-byte command; returns the byte clocked back during the fourth. */
static unsigned char command(void)
{
    unsigned int a = cmd[1] << 8 | cmd[2];
    unsigned long f = (((unsigned long)ext << 16 | a) << 1) % FLASH_SIZE;
    int i;
    if (cmd[0] == 0xAC && cmd[1] == 0x53)
        enabled = 1;
    if (!enabled)
        return cmd[2];
    if (now() < busy_until)
        return cmd[0] == 0xF0 ? 1 : 0xFF;
    switch (cmd[0]) {
    case 0xAC:
        if (cmd[1] == 0x80) {
            memset(flash, 0xFF, FLASH_SIZE);
            save();
            busy_until = now() + 0.009;
        }
        break;
    case 0x40:
    case 0x48:
        page[(cmd[2] * 2 + (cmd[0] == 0x48)) % PAGE_BYTES] = cmd[3];
        break;
    case 0x4C:
        f &= ~(unsigned long)(PAGE_BYTES - 1);
        for (i = 0; i < PAGE_BYTES; i++)
            flash[f + i] &= page[i];
        memset(page, 0xFF, PAGE_BYTES);
        save();
        busy_until = now() + 0.0045;
        break;
    case 0x4D:
        ext = cmd[2];
        break;
    case 0x20:
        return flash[f];
    case 0x28:
        return flash[f + 1];
    case 0xA0:
        return eeprom[a % EEPROM_SIZE];
    case 0xC0:
        eeprom[a % EEPROM_SIZE] = cmd[3];
        save();
        busy_until = now() + 0.009;
        break;
    case 0xC1:
        eepage[cmd[2] % 4] = cmd[3];
        break;
    case 0xC2:
        memcpy(eeprom + (a % EEPROM_SIZE & ~3u), eepage, 4);
        memset(eepage, 0xFF, 4);
        save();
        busy_until = now() + 0.009;
        break;
    case 0xF0:
        return 0;
    }
    return cmd[2];
}

/* One byte clocked out to the reader; while it goes, the byte before it comes back. */
static unsigned char clock_byte(unsigned char b)
{
    unsigned char back;
    if (running || getenv("J2UTIL_NO_MSR"))
        return 0xFF;
    back = nbytes ? cmd[nbytes - 1] : 0;
    cmd[nbytes++] = b;
    if (nbytes == 4) {
        back = command();
        nbytes = 0;
    }
    return back;
}

static void write_reg(unsigned char index, unsigned char data)
{
    if (index == REG_MSR_WRITE) {
        regs[REG_MSR_READ] = clock_byte(data);
        return;
    }
    regs[index] = data;
    if (index == REG_DIR || index == REG_DOUT)
        reset_line();
}

unsigned char Inp(short port)
{
    if (port == 0x62) {
        ec_full = 0;
        return ec_out;
    }
    return port == 0x66 ? ec_full : 0xFF;
}

int Outp(short port, short data)
{
    unsigned char b = (unsigned char)data;
    if (port == 0x66)
        ec_state = b == 0x81 ? 1 : b == 0x80 ? 3 : 0;
    else if (port == 0x62 && ec_state == 1) {
        ec_index = b;
        ec_state = 2;
    } else if (port == 0x62 && ec_state == 2) {
        write_reg(ec_index, data);
        ec_state = 0;
    } else if (port == 0x62 && ec_state == 3) {
        ec_out = regs[b];
        ec_full = 1;
        ec_state = 0;
    }
    return 1;
}
