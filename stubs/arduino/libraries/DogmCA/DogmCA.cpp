/* Stand-in for the DogmCA display library: hands on to its display driver in utility/. */
#include "DogmCA.h"
extern "C" {
#include "dogm.h"
}

void DogmCA::begin()
{
    dogm_init();
}

void DogmCA::text(const char *line)
{
    dogm_text(line);
}
