/* Stand-in for the DogmCA display driver: the display is a device that is not here. */
#include "dogm.h"

void dogm_init(void)
{
}

void dogm_text(const char *line)
{
    (void)line;
}
