' Stand-in for Leadtools (see README, Stand-ins): only the members the program calls.
