' Stand-in for ActiveReports (see README, Stand-ins): only the members the program calls.
