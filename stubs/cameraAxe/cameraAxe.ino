// Stand-in for the CameraAxe firmware, whose sources are not here. The program switches the
// USE_ lines by the menus checked on its Settings tab; the firmware keeps the number of menus
// switched on in EEPROM address 0, shows it and blinks the board's LED.
#define USE_ADVANCEDMENU
#define USE_PROJECTILEMENU
#define USE_VALVEMENU
#define USE_INTERVALOMETERMENU
#define USE_GRAVITYMENU
#define USE_STACKERMENU
#define USE_PANORAMAMENU
#define USE_JOGMENU
#define USE_FIREWORKSMENU
#define USE_FLASH_TEST_MENU
#define USE_ROLLERCOASTERMENU
#define USE_DONGLEMENU

#include <EEPROM.h>
#include <DogmCA.h>

DogmCA display;

void setup()
{
  char line[] = "menus: 0";
  EEPROM.write(0, countMenus());
  line[7] += EEPROM.read(0) % 10;
  display.begin();
  display.text(line);
  LED_DDR |= 1 << LED_BIT;
}

void loop()
{
  LED_PORT ^= 1 << LED_BIT;
  for (volatile long wait = 0; wait < 100000; wait++)
  {
  }
}

byte countMenus()
{
  byte count = 0;
#ifdef USE_ADVANCEDMENU
  count++;
#endif
#ifdef USE_PROJECTILEMENU
  count++;
#endif
#ifdef USE_VALVEMENU
  count++;
#endif
#ifdef USE_INTERVALOMETERMENU
  count++;
#endif
#ifdef USE_GRAVITYMENU
  count++;
#endif
#ifdef USE_STACKERMENU
  count++;
#endif
#ifdef USE_PANORAMAMENU
  count++;
#endif
#ifdef USE_JOGMENU
  count++;
#endif
#ifdef USE_FIREWORKSMENU
  count++;
#endif
#ifdef USE_FLASH_TEST_MENU
  count++;
#endif
#ifdef USE_ROLLERCOASTERMENU
  count++;
#endif
#ifdef USE_DONGLEMENU
  count++;
#endif
  return count;
}
