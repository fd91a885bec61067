' Stand-in for ComponentOne (see README, Stand-ins): only the members the program calls.
