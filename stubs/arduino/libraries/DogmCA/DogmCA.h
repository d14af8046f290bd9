/*
 * Stand-in for the DogmCA display library; the display is a device that is not here, so the
 * text goes nowhere.
 */
#ifndef DogmCA_h
#define DogmCA_h

class DogmCA
{
public:
    void begin();
    void text(const char *line);
};

#endif
