var IP = "%IP%";
var PORT = "%PORT%";
