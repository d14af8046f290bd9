/*
 * Stand-in for the Arduino core, which is not here: only what the stand-in sketch and
 * libraries use. The program's build adds it to the sketch and links main.cpp from core.a.
 */
#ifndef Arduino_h
#define Arduino_h

#include <stdint.h>
#include <avr/io.h>
#include "pins_arduino.h"

typedef uint8_t byte;

#ifdef __cplusplus
void setup(void);
void loop(void);
#endif

#endif
