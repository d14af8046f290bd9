/* Stand-in for the board's pin table: the pin of the board's LED. */
#ifndef pins_arduino_h
#define pins_arduino_h

#define LED_DDR DDRB
#define LED_PORT PORTB
#define LED_BIT 5

#endif
