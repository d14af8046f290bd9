/* Stand-in for the EEPROM library: reads and writes the controller's EEPROM a byte at a time. */
#include <avr/eeprom.h>
#include "EEPROM.h"

uint8_t EEPROMClass::read(int address)
{
    return eeprom_read_byte((const uint8_t *)address);
}

void EEPROMClass::write(int address, uint8_t value)
{
    eeprom_update_byte((uint8_t *)address, value);
}

EEPROMClass EEPROM;
