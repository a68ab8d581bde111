<?xml version="1.0" encoding="utf-8"?>
<!-- Placeholder for the application style library (the original style file is not in the
     sources); the ApplicationStyleLibrary stand-in in stubs/ loads it. -->
<styleLibrary name="Office2013DarkGray" />
