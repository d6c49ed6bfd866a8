/* Stand-in for Windows' kernel32.dll, built to libkernel32.so beside the exe: GetLocaleInfoA alone
   (regset.fLocaleInfo), answered from this process's own locale. A type that POSIX locale data
   does not hold returns 0, as Windows does for a type it lacks. */
#include <langinfo.h>
#include <locale.h>
#include <string.h>

int GetLocaleInfoA(int locale, int lctype, char *data, int size)
{
    const char *value = NULL;
    struct lconv *conv = localeconv();
    int needed;

    if (lctype == 0x0E)                            /* LOCALE_SDECIMAL */
        value = conv->decimal_point;
    else if (lctype == 0x0F)                       /* LOCALE_STHOUSAND */
        value = conv->thousands_sep;
    else if (lctype == 0x14)                       /* LOCALE_SCURRENCY */
        value = conv->currency_symbol;
    else if (lctype >= 0x2A && lctype <= 0x30)     /* LOCALE_SDAYNAME1 (Monday) .. 7 (Sunday) */
        value = nl_langinfo(DAY_1 + (lctype - 0x2A + 1) % 7);
    else if (lctype >= 0x31 && lctype <= 0x37)     /* LOCALE_SABBREVDAYNAME1 .. 7 */
        value = nl_langinfo(ABDAY_1 + (lctype - 0x31 + 1) % 7);
    else if (lctype >= 0x38 && lctype <= 0x43)     /* LOCALE_SMONTHNAME1 .. 12 */
        value = nl_langinfo(MON_1 + lctype - 0x38);
    else if (lctype >= 0x44 && lctype <= 0x4F)     /* LOCALE_SABBREVMONTHNAME1 .. 12 */
        value = nl_langinfo(ABMON_1 + lctype - 0x44);
    if (value == NULL)
        return 0;

    /* The count includes the terminating null; size 0 asks for the count alone. */
    needed = (int)strlen(value) + 1;
    if (size == 0)
        return needed;
    if (needed > size)
        return 0;
    memcpy(data, value, needed);
    return needed;
}
