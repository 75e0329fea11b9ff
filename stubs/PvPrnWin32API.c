/*
 * Stand-in for the label printer's native library (PvPrnWin32API.dll and PvPrnWin32API_x64.dll),
 * which cannot be had here. It is written from the sample programs' declarations alone and drives
 * no printer: each call writes one command line ("Name arg,arg,...\r\n") to the open connection,
 * a file, a device file or a TCP socket. The README says how to use it.
 */
#define _GNU_SOURCE
#include <errno.h>
#include <fcntl.h>
#include <netdb.h>
#include <stdarg.h>
#include <stdint.h>
#include <stdio.h>
#include <stdlib.h>
#include <string.h>
#include <sys/socket.h>
#include <termios.h>
#include <unistd.h>

typedef int BOOL;
typedef uint16_t WCHAR;

static int fd = -1;
static int is_socket;

static BOOL send_all(const char *data, size_t len)
{
    while (len > 0) {
        ssize_t n = is_socket ? send(fd, data, len, MSG_NOSIGNAL) : write(fd, data, len);
        if (n < 0 && errno == EINTR)
            continue;
        if (n <= 0)
            return 0;
        data += n;
        len -= n;
    }
    return 1;
}

/* Writes one command line, fmt and its arguments followed by CR LF. */
static BOOL send_line(const char *fmt, ...)
{
    char *line;
    int len;
    BOOL ok;
    va_list ap;
    if (fd < 0)
        return 0;
    va_start(ap, fmt);
    len = vasprintf(&line, fmt, ap);
    va_end(ap);
    if (len < 0)
        return 0;
    ok = send_all(line, len) && send_all("\r\n", 2);
    free(line);
    return ok;
}

/* A zero-terminated UTF-16 string as a new UTF-8 string, for free(). */
static char *utf8(const WCHAR *s)
{
    size_t n = 0, i;
    char *out, *o;
    while (s && s[n])
        n++;
    out = o = malloc(n * 3 + 1);
    for (i = 0; i < n; i++) {
        uint32_t c = s[i];
        if (c >= 0xD800 && c < 0xDC00 && i + 1 < n && s[i + 1] >= 0xDC00 && s[i + 1] < 0xE000)
            c = 0x10000 + ((c - 0xD800) << 10) + (s[++i] - 0xDC00);
        if (c < 0x80) {
            *o++ = c;
        } else if (c < 0x800) {
            *o++ = 0xC0 | c >> 6;
            *o++ = 0x80 | (c & 0x3F);
        } else if (c < 0x10000) {
            *o++ = 0xE0 | c >> 12;
            *o++ = 0x80 | (c >> 6 & 0x3F);
            *o++ = 0x80 | (c & 0x3F);
        } else {
            *o++ = 0xF0 | c >> 18;
            *o++ = 0x80 | (c >> 12 & 0x3F);
            *o++ = 0x80 | (c >> 6 & 0x3F);
            *o++ = 0x80 | (c & 0x3F);
        }
    }
    *o = 0;
    return out;
}

static speed_t speed_of(int baud)
{
    switch (baud) {
    case 1200: return B1200;
    case 2400: return B2400;
    case 4800: return B4800;
    case 9600: return B9600;
    case 19200: return B19200;
    case 38400: return B38400;
    case 57600: return B57600;
    case 115200: return B115200;
    }
    return B0;
}

static BOOL set_line(int baud, int databits, int parity, int stopbits, int flow)
{
    struct termios t;
    speed_t speed = speed_of(baud);
    if (speed == B0 || tcgetattr(fd, &t) != 0)
        return 0;
    cfmakeraw(&t);
    cfsetispeed(&t, speed);
    cfsetospeed(&t, speed);
    t.c_cflag &= ~(CSIZE | PARENB | PARODD | CSTOPB | CRTSCTS);
    t.c_cflag |= CLOCAL | (databits == 5 ? CS5 : databits == 6 ? CS6 : databits == 7 ? CS7 : CS8);
    if (parity == 1)
        t.c_cflag |= PARENB | PARODD;
    else if (parity == 2)
        t.c_cflag |= PARENB;
    if (stopbits == 2)
        t.c_cflag |= CSTOPB;
    if (flow)
        t.c_cflag |= CRTSCTS;
    return tcsetattr(fd, TCSANOW, &t) == 0;
}

static BOOL connect_tcp(const char *host, int port)
{
    struct addrinfo hints = {0}, *found, *ai;
    char service[16];
    snprintf(service, sizeof service, "%d", port);
    hints.ai_socktype = SOCK_STREAM;
    if (getaddrinfo(host, service, &hints, &found) != 0)
        return 0;
    for (ai = found; ai && fd < 0; ai = ai->ai_next) {
        fd = socket(ai->ai_family, ai->ai_socktype, ai->ai_protocol);
        if (fd >= 0 && connect(fd, ai->ai_addr, ai->ai_addrlen) != 0) {
            close(fd);
            fd = -1;
        }
    }
    freeaddrinfo(found);
    is_socket = fd >= 0;
    return fd >= 0;
}

/* Static, so that the export calls below stay in this library when both copies are loaded. */
static BOOL disconnect(void)
{
    if (fd < 0)
        return 0;
    close(fd);
    fd = -1;
    is_socket = 0;
    return 1;
}

static int connect_port(int nInterface, const char *szPortName, int nBaudRate, int nDataBits, int nParity,
                        int nStopBits, int nFlowControl)
{
    disconnect();
    if (nInterface == 4)
        return connect_tcp(szPortName, nBaudRate) ? 0 : -1;
    if (nInterface != 0 && nInterface != 1 && nInterface != 2 && nInterface != 5)
        return -1;
    fd = open(szPortName, O_WRONLY | O_CREAT | O_APPEND | O_NOCTTY, 0666);
    if (fd >= 0 && isatty(fd) && !set_line(nBaudRate, nDataBits, nParity, nStopBits, nFlowControl))
        disconnect();
    return fd >= 0 ? 0 : -1;
}

BOOL DisconnectPrinter(void)
{
    return disconnect();
}

int ConnectPrinter(int nInterface, const char *szPortName, int nBaudRate, int nDataBits, int nParity,
                   int nStopBits, int nFlowControl)
{
    return connect_port(nInterface, szPortName, nBaudRate, nDataBits, nParity, nStopBits, nFlowControl);
}

int ConnectPrinterW(int nInterface, const WCHAR *szPortName, int nBaudRate, int nDataBits, int nParity,
                    int nStopBits, int nFlowControl)
{
    char *port = utf8(szPortName);
    int result = connect_port(nInterface, port, nBaudRate, nDataBits, nParity, nStopBits, nFlowControl);
    free(port);
    return result;
}

static int from_env(const char *name, int unset)
{
    const char *value = getenv(name);
    if (fd < 0)
        return -1;
    return value && *value ? atoi(value) : unset;
}

int GetPrinterDPI(void)
{
    return from_env("PVPRN_DPI", 203);
}

int CheckStatus(void)
{
    return from_env("PVPRN_STATUS", 0);
}

BOOL Print1DBarcode(int nHorizontalPos, int nVerticalPos, int nBarcodeType, int nNarrowBarWidth,
                    int nWideBarWidth, int nBarcodeHeight, int nRotation, int nHRI, const char *pData)
{
    return send_line("Print1DBarcode %d,%d,%d,%d,%d,%d,%d,%d,%s", nHorizontalPos, nVerticalPos, nBarcodeType,
                     nNarrowBarWidth, nWideBarWidth, nBarcodeHeight, nRotation, nHRI, pData);
}

BOOL PrintDeviceFont(int nHorizontalPos, int nVerticalPos, int nFontName, int nHorizontalMulti,
                     int nVerticalMulti, int nRotation, BOOL bBold, const char *szText)
{
    return send_line("PrintDeviceFont %d,%d,%d,%d,%d,%d,%d,%s", nHorizontalPos, nVerticalPos, nFontName,
                     nHorizontalMulti, nVerticalMulti, nRotation, !!bBold, szText);
}

BOOL PrintDeviceFontW(int nCodePage, int nHorizontalPos, int nVerticalPos, int nFontName, int nHorizontalMulti,
                      int nVerticalMulti, int nRotation, BOOL bBold, const WCHAR *szText)
{
    char *text = utf8(szText);
    BOOL ok = send_line("PrintDeviceFontW %d,%d,%d,%d,%d,%d,%d,%d,%s", nCodePage, nHorizontalPos, nVerticalPos,
                        nFontName, nHorizontalMulti, nVerticalMulti, nRotation, !!bBold, text);
    free(text);
    return ok;
}

BOOL SetConfigOfPrinter(int nSpeed, int nDensity, int nOrientation, BOOL bAutoCut, int nCuttingPeriod,
                        BOOL bBackFeeding)
{
    return send_line("SetConfigOfPrinter %d,%d,%d,%d,%d,%d", nSpeed, nDensity, nOrientation, !!bAutoCut,
                     nCuttingPeriod, !!bBackFeeding);
}

BOOL Prints(int nLabelSet, int nCopiesOfEachLabel)
{
    return send_line("Prints %d,%d", nLabelSet, nCopiesOfEachLabel);
}

BOOL SetCharacterset(int nInternationalCharacterSet, int nCodepage)
{
    return send_line("SetCharacterset %d,%d", nInternationalCharacterSet, nCodepage);
}

BOOL SetPaper(int nHorizontalMagin, int nVerticalMargin, int nPaperWidth, int nPaperLength, int nMediaType,
              int nOffSet, int nGapLengthORThicknessOfBlackLine)
{
    return send_line("SetPaper %d,%d,%d,%d,%d,%d,%d", nHorizontalMagin, nVerticalMargin, nPaperWidth,
                     nPaperLength, nMediaType, nOffSet, nGapLengthORThicknessOfBlackLine);
}

BOOL ClearBuffer(void)
{
    return send_line("ClearBuffer");
}

BOOL PrintBlock(int nHorizontalStartPos, int nVerticalStartPos, int nHorizontalEndPos, int nVerticalEndPos,
                int nOption, int nThickness)
{
    return send_line("PrintBlock %d,%d,%d,%d,%d,%d", nHorizontalStartPos, nVerticalStartPos, nHorizontalEndPos,
                     nVerticalEndPos, nOption, nThickness);
}

BOOL PrintCircle(int nHorizontalStartPos, int nVerticalStartPos, int nDiameter, int nMulti)
{
    return send_line("PrintCircle %d,%d,%d,%d", nHorizontalStartPos, nVerticalStartPos, nDiameter, nMulti);
}

BOOL PrintDirect(const char *pDirectData, BOOL bAddCrLf)
{
    if (fd < 0)
        return 0;
    return send_all(pDirectData, strlen(pDirectData)) && (!bAddCrLf || send_all("\r\n", 2));
}

BOOL PrintTrueFont(int nXPos, int nYPos, const char *strFontName, int nFontSize, int nRotaion, BOOL bItalic,
                   BOOL bBold, BOOL bUnderline, const char *strText, BOOL bDataCompression)
{
    return send_line("PrintTrueFont %d,%d,%s,%d,%d,%d,%d,%d,%s,%d", nXPos, nYPos, strFontName, nFontSize,
                     nRotaion, !!bItalic, !!bBold, !!bUnderline, strText, !!bDataCompression);
}

BOOL PrintTrueFontW(int nXPos, int nYPos, const WCHAR *strFontName, int nFontSize, int nRotaion, BOOL bItalic,
                    BOOL bBold, BOOL bUnderline, const WCHAR *strText, BOOL bDataCompression)
{
    char *font = utf8(strFontName), *text = utf8(strText);
    BOOL ok = send_line("PrintTrueFontW %d,%d,%s,%d,%d,%d,%d,%d,%s,%d", nXPos, nYPos, font, nFontSize, nRotaion,
                        !!bItalic, !!bBold, !!bUnderline, text, !!bDataCompression);
    free(font);
    free(text);
    return ok;
}

BOOL PrintVectorFont(int nXPos, int nYPos, const char *FontSelection, int FontWidth, int FontHeight,
                     const char *RightSideCharSpacing, BOOL bBold, BOOL ReversePrinting, BOOL TextStyle,
                     int Rotation, const char *TextAlignment, int TextDirection, const char *pData)
{
    return send_line("PrintVectorFont %d,%d,%s,%d,%d,%s,%d,%d,%d,%d,%s,%d,%s", nXPos, nYPos, FontSelection,
                     FontWidth, FontHeight, RightSideCharSpacing, !!bBold, !!ReversePrinting, !!TextStyle,
                     Rotation, TextAlignment, TextDirection, pData);
}

BOOL PrintVectorFontW(int nXPos, int nYPos, const char *FontSelection, int FontWidth, int FontHeight,
                      const char *RightSideCharSpacing, BOOL bBold, BOOL ReversePrinting, BOOL TextStyle,
                      int Rotation, const char *TextAlignment, int TextDirection, const WCHAR *pData)
{
    char *data = utf8(pData);
    BOOL ok = send_line("PrintVectorFontW %d,%d,%s,%d,%d,%s,%d,%d,%d,%d,%s,%d,%s", nXPos, nYPos, FontSelection,
                        FontWidth, FontHeight, RightSideCharSpacing, !!bBold, !!ReversePrinting, !!TextStyle,
                        Rotation, TextAlignment, TextDirection, data);
    free(data);
    return ok;
}

BOOL PrintPDF417(int nXPos, int nYPos, int nMaxRow, int nMaxCol, int nECLevel, int nDataType, BOOL bHRI,
                 int nOriginPoint, int nModuleWidth, int nBarHeight, int nRotation, const char *pData)
{
    return send_line("PrintPDF417 %d,%d,%d,%d,%d,%d,%d,%d,%d,%d,%d,%s", nXPos, nYPos, nMaxRow, nMaxCol, nECLevel,
                     nDataType, !!bHRI, nOriginPoint, nModuleWidth, nBarHeight, nRotation, pData);
}

BOOL PrintQRCode(int nXPos, int nYPos, int nModel, int nECCLevel, int nSize, int nRotation, const char *pData)
{
    return send_line("PrintQRCode %d,%d,%d,%d,%d,%d,%s", nXPos, nYPos, nModel, nECCLevel, nSize, nRotation, pData);
}

BOOL PrintDataMatrix(int nXPos, int nYPos, int nSize, BOOL bReverse, int nRotation, const char *pData)
{
    return send_line("PrintDataMatrix %d,%d,%d,%d,%d,%s", nXPos, nYPos, nSize, !!bReverse, nRotation, pData);
}

/* Sends the header line, then the bitmap file's bytes; false when it is not a readable "BM" file. */
static BOOL send_bitmap(const char *name, int x, int y, const char *path, int dither, int compression)
{
    FILE *file;
    long size;
    char *data;
    BOOL ok = 0;
    if (fd < 0 || !(file = fopen(path, "rb")))
        return 0;
    if (fseek(file, 0, SEEK_END) == 0 && (size = ftell(file)) >= 2 && fseek(file, 0, SEEK_SET) == 0
        && (data = malloc(size))) {
        if (fread(data, 1, size, file) == (size_t)size && data[0] == 'B' && data[1] == 'M')
            ok = send_line("%s %d,%d,%d,%d,%ld", name, x, y, dither, !!compression, size) && send_all(data, size);
        free(data);
    }
    fclose(file);
    return ok;
}

BOOL PrintBitmapFile(int nHorizontalStartPos, int nVerticalStartPos, const char *pBitmapFilename, int nDither,
                     BOOL bDataCompression)
{
    return send_bitmap("PrintBitmapFile", nHorizontalStartPos, nVerticalStartPos, pBitmapFilename, nDither,
                       bDataCompression);
}

BOOL PrintBitmapFileW(int nHorizontalStartPos, int nVerticalStartPos, const WCHAR *pBitmapFilename, int nDither,
                      BOOL bDataCompression)
{
    char *path = utf8(pBitmapFilename);
    BOOL ok = send_bitmap("PrintBitmapFileW", nHorizontalStartPos, nVerticalStartPos, path, nDither,
                          bDataCompression);
    free(path);
    return ok;
}
