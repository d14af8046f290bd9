/* Stand-in for the DogmCA display driver: the display is a device that is not here. */
void dogm_init(void);
void dogm_text(const char *line);
