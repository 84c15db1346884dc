' Stand-in for Dart PowerTCP Sockets (commercial, not served): a small replacement over System.Net.Sockets.
