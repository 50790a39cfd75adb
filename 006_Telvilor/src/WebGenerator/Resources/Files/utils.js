// Functions that the generated pages call. A command goes to the unit at IP:PORT
// (ethernetConfig.js) through the WebAccess applet in the hidden frame of index.htm.
var tabs = ["master"];

function el(id) { return document.getElementById(id); }

function send(cmd) {
    var applet = null;
    try { applet = top.applet.document.applets[0]; } catch (e) { }
    if (applet && applet.send) return applet.send(IP, PORT, cmd + "\r");
    if (window.console) console.log("not sent, no applet: " + cmd);
    return null;
}

function login(form) {
    send("#LOGIN " + form.user.value + "," + form.pass.value);
    location.href = "deviceList.htm";
    return false;
}

function setPassword(form, unit) {
    send("#PASS " + (unit ? unit + "," : "") + "USER," + form.pass.value);
    return false;
}

function getSlaveID(id) { tabs.push(id); }

function showTab(id) {
    for (var i = 0; i < tabs.length; i++) el("tab" + tabs[i]).style.display = tabs[i] == id ? "block" : "none";
}

function sendCommand(port, name) { send("#SEND " + port + "," + name); }

function runMacro(name) { send("#MACRO " + name); }

function switchPower(img, port, on, off) {
    if (!port) return;
    var isOn = img.src.indexOf("green.png") >= 0;
    send("#SEND " + port + "," + (isOn ? off : on));
    img.src = isOn ? "red.png" : "green.png";
}

function getPowerStatus(id) {
    var reply = send("#POWER? " + id);
    if (reply != null) el(id.replace(/:/g, "_") + "power").src = /on/i.test(reply) ? "green.png" : "red.png";
}

function getMaxLampLife(id) {
    var reply = send("#LAMP? " + id);
    if (reply != null) el(id.replace(/:/g, "_") + "lamp").innerHTML = reply;
}

function getLcd(num) {
    var reply = send("#LCD? " + unit + "," + num);
    if (reply != null) el("label" + num).innerHTML = reply;
}

function getValue(unitId, name, port, id) {
    var reply = send("#" + name + "? " + unitId + "," + port);
    if (reply != null) el(id).value = reply;
}

// A configurable button toggles on its own; on a switcher unit a grouped button turns the
// others of its group off.
function sendBTNClick(unitId, num, id, behavior) {
    send("#BTN " + unitId + "," + num + "," + behavior);
    el(id).className = el(id).className == "rcbtn" ? "rcbtn on" : "rcbtn";
}

function sendAVClick(unitId, num, id, behavior) {
    send("#BTN " + unitId + "," + num + "," + behavior);
    var group = id.substring(id.indexOf("grp"));
    var links = document.getElementsByTagName("a");
    for (var i = 0; i < links.length; i++) {
        if (isSwitcher && links[i].id.indexOf("btn") == 0 && links[i].id.substring(links[i].id.indexOf("grp")) == group)
            links[i].className = "rcbtn";
    }
    el(id).className = "rcbtn on";
}

function turnKnob(id, unitId, name, step, min, max) {
    var value = Math.min(max, Math.max(min, parseInt(el(id + "val").innerHTML) + step));
    el(id + "val").innerHTML = value;
    send("#" + name + " " + unitId + "," + value);
}

function setLevel(input, unitId, name) {
    el(input.id + "val").innerHTML = input.value;
    send("#" + name + " " + unitId + "," + input.value);
}

function setCheck(unitId, name, port, checked) { send("#" + name + " " + unitId + "," + port + "," + (checked ? 1 : 0)); }

function setRadio(unitId, name, value) { send("#" + name + " " + unitId + "," + value); }

function getMN(name, userName) { return { name: name, userName: userName }; }

// One row per day of the week, or per date of this month: a macro, a time and an add link.
function drawScheduler(tableId, month) {
    var table = el(tableId), now = new Date(), rows = [];
    if (month) {
        for (var d = new Date(now.getFullYear(), now.getMonth(), 1); d.getMonth() == now.getMonth(); d.setDate(d.getDate() + 1))
            rows.push({ key: d.getDate(), text: d.getDate() + " " + dayNames[d.getDay()] });
    } else {
        for (var i = 0; i < 7; i++) {
            var day = mondayFirst ? (i + 1) % 7 : i;
            rows.push({ key: dayNames[day], text: dayNames[day] });
        }
    }
    for (var r = 0; r < rows.length; r++) {
        var options = "";
        for (var m = 0; m < macros.length; m++) options += "<option value='" + macros[m].name + "'>" + macros[m].userName + "</option>";
        var row = table.insertRow(-1);
        row.insertCell(-1).innerHTML = rows[r].text;
        row.insertCell(-1).innerHTML = "<select id='m" + r + "'>" + options + "</select> <input id='t" + r + "' type='time' value='08:00' />";
        row.insertCell(-1).innerHTML = "<a href=\"javascript:addTask('" + rows[r].key + "', " + r + ")\"><img src='addIcon.png' alt='+' />+</a>";
    }
}

function addTask(day, row) { send("#TASK " + day + "," + el("t" + row).value + "," + el("m" + row).value); }
