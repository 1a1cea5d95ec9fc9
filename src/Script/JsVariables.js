// Values the page's scripts share.
var ModuleName = '';

function AssignToModuleName(name) {
    ModuleName = name;
}
