// Shows a message that the page sends back, such as ShowError('Error', 'Failed to Fill Forms.').
function ShowError(title, message) {
    alert(title + ': ' + message);
}
