' Stand-in for RapidSpell (see README, Stand-ins): only the members the program calls.
