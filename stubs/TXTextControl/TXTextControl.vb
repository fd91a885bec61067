' Stand-in for TXTextControl (see README, Stand-ins): only the members the program calls.
