/* Stand-in for SheepSmartCard.dll, the IC-card reader library (a device, which is not rebuilt here).
   The card on the reader is a file that the environment variable SMARTCARD_FILE names; its first line is
   the card's UID. GetSmartCardUID(buffer) writes the UID into the buffer and returns 0; it returns 100
   (no card) when the file is missing or empty, and 200 (no reader) when SMARTCARD_FILE is unset. */
#include <stdio.h>
#include <stdlib.h>
#include <string.h>

int GetSmartCardUID(char *uid)
{
    const char *name = getenv("SMARTCARD_FILE");
    char line[128] = "";
    FILE *f;

    if (name == NULL)
        return 200;
    f = fopen(name, "r");
    if (f == NULL)
        return 100;
    if (fgets(line, sizeof line, f) == NULL)
        line[0] = '\0';
    fclose(f);
    line[strcspn(line, "\r\n")] = '\0';
    if (line[0] == '\0')
        return 100;
    strcpy(uid, line);
    return 0;
}
