/* Stand-in for the Arduino core: runs the sketch's setup once and its loop for ever. */
#include "Arduino.h"

int main(void)
{
    setup();
    for (;;)
        loop();
    return 0;
}
