/* Stand-in for the EEPROM library: reads and writes the controller's EEPROM a byte at a time. */
#ifndef EEPROM_h
#define EEPROM_h

#include <stdint.h>

class EEPROMClass
{
public:
    uint8_t read(int address);
    void write(int address, uint8_t value);
};

extern EEPROMClass EEPROM;

#endif
