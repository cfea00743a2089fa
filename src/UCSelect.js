// Client scripts of UCSelect: move options between its two lists and reorder the chosen list.
// Each move function returns how many options it moved (0 when nothing moved).

// Moves the selected options of objFrom (every option when blnAll is true) to the end of objTo.
function moveOpt(objFrom, objTo, blnAll) {
    var intCount = 0;
    for (var i = 0; i < objFrom.options.length; i++) {
        if (blnAll || objFrom.options[i].selected) {
            objTo.appendChild(objFrom.options[i]);
            i--;
            intCount++;
        }
    }
    return intCount;
}

// Moves the selected options up one place.
function putUp(objList) {
    var intCount = 0;
    for (var i = 1; i < objList.options.length; i++) {
        var objOpt = objList.options[i];
        if (objOpt.selected && !objList.options[i - 1].selected) {
            objList.insertBefore(objOpt, objList.options[i - 1]);
            intCount++;
        }
    }
    return intCount;
}

// Moves the selected options down one place.
function putDn(objList) {
    var intCount = 0;
    for (var i = objList.options.length - 2; i >= 0; i--) {
        var objOpt = objList.options[i];
        if (objOpt.selected && !objList.options[i + 1].selected) {
            objList.insertBefore(objList.options[i + 1], objOpt);
            intCount++;
        }
    }
    return intCount;
}

// Moves the selected options to the top, keeping their order.
function putUpEnd(objList) {
    var intCount = 0;
    var intPos = 0;
    for (var i = 0; i < objList.options.length; i++) {
        var objOpt = objList.options[i];
        if (objOpt.selected) {
            if (i != intPos) {
                objList.insertBefore(objOpt, objList.options[intPos]);
                intCount++;
            }
            intPos++;
        }
    }
    return intCount;
}

// Moves the selected options to the bottom, keeping their order.
function putDnEnd(objList) {
    var intCount = 0;
    var intPos = objList.options.length - 1;
    for (var i = intPos; i >= 0; i--) {
        var objOpt = objList.options[i];
        if (objOpt.selected) {
            if (i != intPos) {
                objList.insertBefore(objOpt, objList.options[intPos].nextSibling);
                intCount++;
            }
            intPos--;
        }
    }
    return intCount;
}

// Returns the values of the selected options (of every option when blnAll is true), joined by ",".
function getSeleOptVal(objList, blnAll) {
    var arrVal = [];
    for (var i = 0; i < objList.options.length; i++) {
        if (blnAll || objList.options[i].selected) {
            arrVal.push(objList.options[i].value);
        }
    }
    return arrVal.join(",");
}
