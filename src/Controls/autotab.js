// Moves the cursor to the next field once a field holds its length of characters.
// onKeyDown: TabNext(this, 'down', length) notes the length before the key; onKeyUp: TabNext(this, 'up', length, next) moves on.
function TabNext(field, direction, length, next) {
    if (direction == 'down') {
        field.lengthBefore = field.value.length;
    } else if (next && field.value.length >= length && field.value.length != field.lengthBefore) {
        next.focus();
        next.select();
    }
}
